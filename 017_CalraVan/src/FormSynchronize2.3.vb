' Sets up the project synchronisation form: it localises every caption, fills the run-mode and
' data-owner dropdowns, and preselects a run mode and search text from the data the user already
' has open. The run mode comes from InitialRunMode when one is set, otherwise from the format of
' the database in GlobalSettings.cFormData. That mode and format then decide which database
' dropdown gets the current database and which key columns of the selected rows build the search
' string. Option Compare Text makes every "=" string test and InStr call here case-insensitive.
Option Compare Text

#Region "Imports"

Imports LogUtilities.LogDebug
Imports MetaDataUtilities2
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports Utilities
Imports DBUtilities

#End Region ' Imports

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds both dropdown tables from scratch on each call, in Danish when
    ''' GlobalSettings.sys.Setup is "DK" and in English otherwise. The table is bound only after it
    ''' is filled, so the dropdown never shows a partial list.
    ''' </summary>
    Private Sub Language()

        ' Language
        ' ========
        Dim RM As New DataTable ' Dropdown RunMode
        ' The RunMode column is Integer so the keys match the integers that FormLoad assigns to
        ' RunMode.SelectedValue.
        RM.Columns.Add("RunMode", GetType(Integer))
        RM.Columns.Add("Description", GetType(String))
        ' Because of Option Compare Text, a Setup value of "dk" also selects the Danish texts.
        If GlobalSettings.sys.Setup = "DK" Then
            Text = "Synkroniser Projekter"
            lblImportDef.Text = "Overførelse:"
            lblDB1.Text = "Database 1 (Fra):"
            lblDB2.Text = "Database 2 (Til):"
            Me.LblProject.Text = "Projekt (Til):"
            lblSearch.Text = "Søgestreng: (Jokertegn = %)"
            lblNewData.Text = "Data i 1. ikke i 2."
            lblModifiedData.Text = "Ændrede Data"
            lblDeletedData.Text = "Data i 2. ikke i 1."
            ActiveFilter.Text = "Vis kun nye eller opdaterede data?"
            CompareUsingProjectNo.Text = "Sammenlign data vha. projektnr., punktnr., prøvenr. etc.?"
            CheckAllowInserts.Text = "Tillad indsættelse af nye rækker?"
            CheckAllowUpdates.Text = "Tillad opdatering af eksisterende rækker?"
            CheckOverwriteIfNull.Text = "Overskriv data med null værdier?"
            CheckPointsOnly.Text = "Medtag kun projekt og punkt oplysninger?"
            CheckUpdateCoordinatesOnly.Text = "Opdater kun koordinater og koter?"
            SearchUsingCoordinates.Text = "Søg punkter vha. koordinater?"
            CheckActivePointsOnly.Text = "Medtag kun aktive punkter?"
            CheckIncludeAnalysisSamples.Text = "Medtag analyseprøver?"
            CheckActiveSamplesOnly.Text = "Medtag kun aktive og godkendte analyseprøver?"
            CheckIncludeWaterLevels.Text = "Medtag pejlinger?"
            CheckIncludeDocuments.Text = "Medtag datafiler og profiler?"
            CheckSaveJupiterkeys.Text = "Gem Jupiter Nøgler?"
            bSearch.Text = "Søg"
            bSynchronize.Text = "Synkroniser"
            bExit.Text = "Exit"
            ' Rows are added in display order, not key order: 0, 1, 2, 9, 3, 4, 5, 8. Key 0 with
            ' an empty description gives a blank first entry, and no row has keys 6 or 7.
            dbMisc.AddDataRow(RM, 0, "")
            dbMisc.AddDataRow(RM, 1, "Overfør Lokaliteter fra Jar til CalraVan Projekter")
            dbMisc.AddDataRow(RM, 2, "Overfør Projekter fra CalraVan til CalraVan")
            dbMisc.AddDataRow(RM, 9, "Fusionere CalraVan Punkter")
            dbMisc.AddDataRow(RM, 3, "Overfør Projekter fra CalraVan til Jupiter - Lokaliteter")
            dbMisc.AddDataRow(RM, 4, "Overfør Lokaliteter fra Jupiter til CalraVan - Projekter")
            dbMisc.AddDataRow(RM, 5, "Overfør Anlæg fra Jupiter til CalraVan - Projekter")
            dbMisc.AddDataRow(RM, 8, "Overfør Data fra Jupiter til Jupiter")
            ' Both language branches add the same RunMode keys, so a value chosen in FormLoad
            ' matches an entry in either language.
            LblDataOwnerList.Text = "Dataejer"
        Else
            Text = "Synchronize Projects"
            lblImportDef.Text = "Import Type:"
            lblDB1.Text = "Database 1 (From):"
            lblDB2.Text = "Database 2 (To):"
            Me.LblProject.Text = "Project (To):"
            lblSearch.Text = "Search String: (Wildcard = %)"
            lblNewData.Text = "Data in 1. not in 2"
            lblModifiedData.Text = "Modified Data"
            lblDeletedData.Text = "Data in 2. not in 1."
            ActiveFilter.Text = "Display new or modified data only?"
            CompareUsingProjectNo.Text = "Compare data using project no., point no., sample no. etc.?"
            CheckAllowInserts.Text = "Allow insert of new rows?"
            CheckAllowUpdates.Text = "Allow updates of existing rows?"
            CheckOverwriteIfNull.Text = "Overwrite data with null values?"
            CheckPointsOnly.Text = "Project and point information only?"
            CheckUpdateCoordinatesOnly.Text = "Update coordinates only?"
            SearchUsingCoordinates.Text = "Search points using coordinates?"
            CheckActivePointsOnly.Text = "Active points only?"
            CheckIncludeAnalysisSamples.Text = "Include analysis samples?"
            CheckActiveSamplesOnly.Text = "Active and approved analysis samples only?"
            CheckIncludeWaterLevels.Text = "Include water levels?"
            CheckIncludeDocuments.Text = "Include data files og logs?"
            CheckSaveJupiterkeys.Text = "Save Jupiter Keys?"
            bSearch.Text = "Search"
            bSynchronize.Text = "Synchronize"
            bExit.Text = "Exit"
            ' The English branch repeats the Danish key list one for one, so both languages offer
            ' the same modes in the same order.
            dbMisc.AddDataRow(RM, 0, "")
            dbMisc.AddDataRow(RM, 1, "Move Locations from Jar to CalraVan Projects")
            dbMisc.AddDataRow(RM, 2, "Move Projects from CalraVan to CalraVan")
            dbMisc.AddDataRow(RM, 9, "Merge CalraVan Punkter")
            dbMisc.AddDataRow(RM, 3, "Move Projects from CalraVan to Jupiter - Locations")
            dbMisc.AddDataRow(RM, 4, "Move Locations from Jupiter to CalraVan - Projects")
            dbMisc.AddDataRow(RM, 5, "Move Water Works from Jupiter to CalraVan - Projects")
            dbMisc.AddDataRow(RM, 8, "Overfør Data fra Jupiter til Jupiter")
            LblDataOwnerList.Text = "Data Owner"
        End If
        ' ValueMember and DisplayMember must name columns that exist in RM, otherwise binding
        ' cannot resolve SelectedValue.
        RunMode.DataSource = RM
        RunMode.ValueMember = "RunMode"
        RunMode.DisplayMember = "Description"

        ' DataOwner List
        Dim DOL As New DataTable
        ' The data-owner codes are two-letter strings, and the description shows the code in
        ' brackets, so the stored value stays visible to the user.
        DOL.Columns.Add("Code", GetType(String))
        DOL.Columns.Add("Description", GetType(String))
        ' The placeholder row has an empty code and comes first, so index 0 means that no data
        ' owner has been chosen.
        dbMisc.AddDataRow(DOL, "", " Vælg Dataejer")
        dbMisc.AddDataRow(DOL, "BB", "Brøndborer (BB)")
        dbMisc.AddDataRow(DOL, "GE", "GEUS (GE)")
        dbMisc.AddDataRow(DOL, "KO", "Kommune (KO)")
        dbMisc.AddDataRow(DOL, "MC", "Miljøcenter (MC)")
        dbMisc.AddDataRow(DOL, "MS", "Miljøstyrelsen (MS)")
        dbMisc.AddDataRow(DOL, "NS", "Naturstyrelsen (NS)")
        dbMisc.AddDataRow(DOL, "RE", "Region (RE)")
        dbMisc.AddDataRow(DOL, "RG", "Rådgiver (RG)")
        dbMisc.AddDataRow(DOL, "VV", "Vandværk (VV)")
        DataOwnerList.DataSource = DOL
        DataOwnerList.ValueMember = "Code"
        DataOwnerList.DisplayMember = "Description"
        ' Selecting index 0 starts the list on the empty-code placeholder rather than on a real
        ' owner.
        DataOwnerList.SelectedIndex = 0

        ' Parent Text must be set as it is used for dockable Forms
        If Not IsNothing(Parent) Then Parent.Text = Text

    End Sub

    ''' <summary>
    ''' Runs FormLoad before it sizes the labels. The label geometry depends only on the split
    ''' panels, not on the run mode chosen.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormLoad()
        ' Maximum Width on Labels
        lblDB1A.Width = RadSplitContainer.SplitPanels(2).Left - 10

        ' This second assignment decides the final width: the label spans split panels 2 and 3
        ' together.
        lblDB1A.Width = RadSplitContainer.SplitPanels(2).Width + RadSplitContainer.SplitPanels(3).Width

        ' SplitPanels(2).Left is relative to the container, so the container's own Left is added
        ' to place lblDB2A in form coordinates over panel 2.
        lblDB2A.Left = RadSplitContainer.Left + RadSplitContainer.SplitPanels(2).Left
    End Sub

    ''' <summary>
    ''' Public so the form can be re-initialised from outside as well as from Load. Every step sits
    ''' in one Try, so an exception anywhere stops the rest of the setup and is only shown in a
    ''' message box.
    ''' </summary>
    Public Sub FormLoad()

        ' -1 means that no mode applies. It stays -1 when InitialRunMode is unset and the database
        ' format is none of the three tested, and then no selection branch below matches.
        Dim RunModeDefined As Integer = -1
        Try

            ' If a Group of Boreholes has been selected in CanvasTree
            ' =======================================================
            If InitialRunMode > -1 Then
                ' An explicit InitialRunMode wins over the database format. This is the only way
                ' to reach modes such as 3 or 5 here.
                RunModeDefined = InitialRunMode
            ElseIf GlobalSettings.cFormData.DB.DBFormat.DBFormat = "CalraVan" Then
                RunModeDefined = 2 ' CalraVan
            ElseIf GlobalSettings.cFormData.DB.DBFormat.DBFormat = "JupiterXL" Then
                RunModeDefined = 4 ' or 5 Jupiter
            ElseIf GlobalSettings.cFormData.DB.DBFormat.DBFormat = "Jar" Then
                RunModeDefined = 1 ' Jar
            End If

            ' Select RunMode if Defined
            RunMode.SelectedValue = RunModeDefined
            ' The handler is invoked directly with Nothing for both sender and e, after
            ' SelectedValue has been set, so it sees the mode chosen above.
            RunMode_SelectedValueChanged(Nothing, Nothing)

            ' Filter Types to show only SupersetType
            DBTree1.TreeViewElement.FilterPredicate = AddressOf Me.FilterNode

            ' Prepare Form
            DBTree1.Nodes.Clear()
            ' Both trees and property grids are emptied after the filter predicate is attached, so
            ' nodes added later are filtered.
            PropertyGrid1.SelectedObject = Nothing
            DBTree2.Nodes.Clear()
            PropertyGrid2.SelectedObject = Nothing

            ' if called from canvastree define project using FileId 
            If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then Exit Sub
            ' A CalraVan database gives mode 2 by default. Mode 3 only gets here through
            ' InitialRunMode.
            If (RunModeDefined = 2 Or RunModeDefined = 3) AndAlso GlobalSettings.cFormData.DB.DBFormat.DBFormat = "CalraVan" Then
                ' In this branch the open CalraVan database is the source side, so it goes into
                ' DBName1.
                DBName1.SelectedValue = GlobalSettings.cFormData.DB.DBShort
                SearchText.Text = ""
                Dim sCalraVanProjectNo As String = ""
                Dim sJupiterBoreHoleNo As String = ""
                Dim sPointId As String = ""
                Dim sSampleId As String = ""

                ' Every selected row adds its ProjectNo, PointId and SampleId to three separate
                ' lists, one for each column present in the table. The lists are joined only after
                ' the loop.
                For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                    ' Show CalraVan Selection
                    ' ----------------------------------
                    If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectNo") Then
                        ' ProjectNo is read through the raw Item value assigned to a String, while
                        ' PointId and SampleId go through ToString.
                        Dim sValue As String = DR.Item("ProjectNo")
                        If sCalraVanProjectNo = "" Then
                            ' With rows P1, P1, P2 and no PointId or SampleId column, the
                            ' search text becomes "CalraVan ProjectNo's: 'P1','P2'".
                            sCalraVanProjectNo = "CalraVan ProjectNo's: '" & sValue & "'"
                        Else
                            ' Duplicates are found by searching for the value with its quotes.
                            ' With 'P1' already listed, another P1 is skipped but P10 is still
                            ' added.
                            If InStr(sCalraVanProjectNo, "'" & sValue & "'") = 0 Then sCalraVanProjectNo = sCalraVanProjectNo & ",'" & sValue & "'"
                        End If
                    End If
                    If GlobalSettings.cFormData.DTab.Columns.Contains("PointId") Then
                        Dim sValue As String = DR.Item("PointId").ToString
                        If sPointId = "" Then
                            ' Ids are wrapped as '{id}' for the search text. With one PointId
                            ' g and ProjectNo P1, the text becomes "CalraVan ProjectNo's:
                            ' 'P1'; PointId's: '{g}'".
                            sPointId = "PointId's: " & "'{" & sValue & "}'"
                        Else
                            ' For Ids the search uses the bare value, so a value is appended only
                            ' when it does not yet occur anywhere in the list.
                            If InStr(sPointId, sValue) = 0 Then sPointId = sPointId & ",'{" & sValue & "}'"
                        End If
                    End If
                    If GlobalSettings.cFormData.DTab.Columns.Contains("SampleId") Then
                        Dim sValue As String = DR.Item("SampleId").ToString
                        If sSampleId = "" Then
                            ' Same format as PointId: a row with SampleId s gives "SampleId's:
                            ' '{s}'", and later Ids are appended as ",'{s2}'".
                            sSampleId = "SampleId's: " & "'{" & sValue & "}'"
                        Else
                            If InStr(sSampleId, sValue) = 0 Then sSampleId = sSampleId & ",'{" & sValue & "}'"
                        End If
                    End If

                Next

                ' Show Results
                SearchText.Text = sCalraVanProjectNo
                If sJupiterBoreHoleNo <> "" Then
                    SearchText.Text = SearchText.Text & "; " & sJupiterBoreHoleNo
                End If
                ' The parts are joined with "; " in a fixed order: project numbers, then points,
                ' then samples. Example: P1 with one point g gives "CalraVan ProjectNo's: 'P1';
                ' PointId's: '{g}'".
                If sPointId <> "" Then
                    SearchText.Text = SearchText.Text & "; " & sPointId
                End If
                If sSampleId <> "" Then
                    SearchText.Text = SearchText.Text & "; " & sSampleId
                End If

                If GlobalSettings.cFormData.DTab.Columns.Contains("PointId") Then
                    ' With a point column present, the active-points-only filter is cleared so
                    ' that the selected points are not filtered out.
                    CheckActivePointsOnly.Checked = False
                    If Not IsNothing(GlobalSettings.cFormData.DataRow) Then
                        ' TargetPointId comes from the current row of cFormData, not from the list
                        ' of selected rows.
                        TargetPointId = GlobalSettings.cFormData.DataRow.Item("PointId")
                    End If
                End If

            ElseIf RunModeDefined = 1 AndAlso GlobalSettings.cFormData.DB.DBFormat.DBFormat = "Jar" Then
                ' The open Jar database is the source in mode 1, so it fills DBName1.
                DBName1.SelectedValue = GlobalSettings.cFormData.DB.DBShort
                SearchText.Text = ""

                ' Find Jar Lokalitet
                ' ------------------
                If GlobalSettings.cFormData.DTab.Columns.Contains("Lokalitet") Then
                    For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                        ' Show CalraVan Selection
                        ' ----------------------------------
                        Dim sValue As String = DR.Item("Lokalitet")
                        If SearchText.Text = "" Then
                            ' Localities are quoted. Rows L1, L2 give "Jar Localities: 'L1','L2'".
                            SearchText.Text = "Jar Localities: " & "'" & sValue & "'"
                        Else
                            If InStr(SearchText.Text, sValue) = 0 Then SearchText.Text = SearchText.Text & ",'" & sValue & "'"
                        End If
                    Next
                End If
            ElseIf RunModeDefined = 1 AndAlso GlobalSettings.cFormData.DB.DBFormat.DBFormat = "CalraVan" Then
                ' Here the selection comes from the target side of a Jar to CalraVan
                ' transfer, so the current database fills DBName2, not DBName1.
                DBName2.SelectedValue = GlobalSettings.cFormData.DB.DBShort
                SearchText.Text = ""

                ' Find Jar Lokalitet
                ' ------------------
                If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectNo") Then
                    ' ProjectNo values from the CalraVan side are listed under the same "Jar
                    ' Localities:" prefix and with the same quoting as the Jar branch.
                    For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                        ' Show CalraVan Selection
                        ' ----------------------------------
                        Dim sValue As String = DR.Item("ProjectNo")
                        If SearchText.Text = "" Then
                            SearchText.Text = "Jar Localities: " & "'" & sValue & "'"
                        Else
                            If InStr(SearchText.Text, sValue) = 0 Then SearchText.Text = SearchText.Text & ",'" & sValue & "'"
                        End If
                    Next
                End If
            ElseIf (RunModeDefined = 4 Or RunModeDefined = 5) AndAlso GlobalSettings.cFormData.DB.DBFormat.DBFormat = "JupiterXL" Then
                DBName1.SelectedValue = GlobalSettings.cFormData.DB.DBShort
                SearchText.Text = ""
                ' Only the first key column found is used, tested in the order SampleSiteId,
                ' BOREHOLENO, PlantId, LOCALITYIDENT. DataColumnCollection falls back to a
                ' case-insensitive name match, so "BOREHOLENO" and DR.Item("BoreholeNo") resolve
                ' to the same column.
                If GlobalSettings.cFormData.DTab.Columns.Contains("SampleSiteId") Then

                    For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                        ' Show CalraVan Selection
                        ' ----------------------------------
                        Dim sValue As String = DR.Item("SampleSiteId")
                        If SearchText.Text = "" Then
                            ' SampleSiteIds are listed without quotes. Rows 12 and 13 give
                            ' "Jupiter SampleSiteId's: 12,13".
                            SearchText.Text = "Jupiter SampleSiteId's: " & sValue
                        Else
                            If InStr(SearchText.Text, sValue) = 0 Then SearchText.Text = SearchText.Text & "," & sValue
                        End If
                    Next

                ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("BOREHOLENO") Then

                    ' Borehole numbers are quoted, unlike SampleSiteId and PlantId.
                    For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                        ' Show CalraVan Selection
                        ' ----------------------------------
                        Dim sValue As String = DR.Item("BoreholeNo")
                        If SearchText.Text = "" Then
                            SearchText.Text = "Jupiter BoreholeNo's: " & "'" & sValue & "'"
                        Else
                            If InStr(SearchText.Text, sValue) = 0 Then SearchText.Text = SearchText.Text & ",'" & sValue & "'"
                        End If
                    Next

                ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("PlantId") Then

                    ' PlantIds are unquoted, like SampleSiteIds.
                    For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                        ' Show CalraVan Selection
                        ' ----------------------------------
                        Dim sValue As String = DR.Item("PlantId")
                        If SearchText.Text = "" Then
                            SearchText.Text = "Jupiter PlantId's: " & sValue
                        Else
                            If InStr(SearchText.Text, sValue) = 0 Then SearchText.Text = SearchText.Text & "," & sValue
                        End If
                    Next

                ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("LOCALITYIDENT") Then

                    ' Localities are quoted, like borehole numbers.
                    For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                        ' Show CalraVan Selection
                        ' ----------------------------------
                        Dim sValue As String = DR.Item("LOCALITYIDENT")
                        If SearchText.Text = "" Then
                            SearchText.Text = "Jupiter Localities: " & "'" & sValue & "'"
                        Else
                            If InStr(SearchText.Text, sValue) = 0 Then SearchText.Text = SearchText.Text & ",'" & sValue & "'"
                        End If
                    Next

                End If

            ElseIf (RunModeDefined = 4 Or RunModeDefined = 5) AndAlso GlobalSettings.cFormData.DB.DBFormat.DBFormat = "CalraVan" Then
                ' CalraVan is the target in modes 4 and 5, so the current database fills
                ' DBName2.
                DBName2.SelectedValue = GlobalSettings.cFormData.DB.DBShort
                SearchText.Text = ""
                ' PublicNo is preferred over BoreholeNo. Either column is passed with PointNo to
                ' Strings.nz, and the result goes through Strings.GetDGUNr before it is listed as
                ' a Jupiter borehole number.
                If GlobalSettings.cFormData.DTab.Columns.Contains("PublicNo") Then

                    For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                        ' Show CalraVan Selection
                        ' ----------------------------------
                        Dim sValue As String = Strings.GetDGUNr(Strings.nz(DR.Item("PublicNo"), DR.Item("PointNo")))
                        If SearchText.Text = "" Then
                            SearchText.Text = "Jupiter BoreholeNo's: " & "'" & sValue & "'"
                        Else
                            If InStr(SearchText.Text, sValue) = 0 Then SearchText.Text = SearchText.Text & ",'" & sValue & "'"
                        End If
                    Next

                ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("BoreholeNo") Then

                    ' Same as the PublicNo loop, with BoreholeNo as the first argument to
                    ' Strings.nz. The table must also contain a PointNo column, or
                    ' DR.Item("PointNo") throws.
                    For Each DR As DataRow In GlobalSettings.cFormData.DataRows
                        ' Show CalraVan Selection
                        ' ----------------------------------
                        Dim sValue As String = Strings.GetDGUNr(Strings.nz(DR.Item("BoreholeNo"), DR.Item("PointNo")))
                        If SearchText.Text = "" Then
                            SearchText.Text = "Jupiter BoreholeNo's: " & "'" & sValue & "'"
                        Else
                            If InStr(SearchText.Text, sValue) = 0 Then SearchText.Text = SearchText.Text & ",'" & sValue & "'"
                        End If
                    Next

                End If
            End If

        Catch ex As Exception

            ' The full exception text, stack trace included, is shown to the user. The form then
            ' stays open with whatever setup ran before the failure.
            MsgBox(ex.ToString)

        End Try
    End Sub

End Class ' FormSynchronize2
