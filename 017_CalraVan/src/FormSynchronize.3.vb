' Sets up and lays out the synchronization form, which transfers project, location and point data
' from one database to another. Language fills in the labels and the two pick lists in Danish or
' English, and FormLoad clears both trees and property grids before presetting the run mode,
' source database, search text and target point from the data form cFormData. The Load and Resize
' handlers keep the two database header labels aligned with the split panels, and the Search
' button runs a search. With Option Compare Text, every string "=" and InStr test in the file
' ignores case.
Option Compare Text

Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports DBUtilities

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Both language branches fill the same RunMode table, so the list always holds one blank row
    ''' (value 0) followed by codes 1, 2, 9, 3, 4 and 5, in that order. The list is shown in
    ''' insertion order, not sorted by code.
    ''' </summary>
    Private Sub Language()
        Dim dTab As New DataTable
        dTab.Columns.Add("RunMode", GetType(Integer))
        dTab.Columns.Add("Description", GetType(String))

        ' Because of Option Compare Text, "dk" selects the Danish branch as well.
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Synkroniser Projekter"
            Me.lblImportDef.Text = "Overførelse:"
            Me.lblDB1.Text = "Database 1 (Fra):"
            Me.lblDB2.Text = "Database 2 (Til):"
            Me.lblSearch.Text = "Søgestreng:" & vbCrLf & "(Jokertegn = %)"
            Me.lblNewData.Text = "Data i 1. ikke i 2."
            Me.lblModifiedData.Text = "Ændrede Data"
            Me.lblDeletedData.Text = "Data i 2. ikke i 1."

            Me.ActiveFilter.Text = "Vis kun nye eller opdaterede data?"
            Me.CompareUsingProjectNo.Text = "Sammenlign data vha. projektnr., punktnr., prøvenr. etc.?"
            Me.CheckAllowInserts.Text = "Tillad indsættelse af nye rækker?"
            Me.CheckAllowUpdates.Text = "Tillad opdatering af eksisterende rækker?"
            Me.CheckOverwriteIfNull.Text = "Overskriv data med null værdier?"
            Me.CheckPointsOnly.Text = "Medtag kun projekt og punkt oplysninger?"
            Me.CheckUpdateCoordinatesOnly.Text = "Opdater kun koordinater og koter?"
            Me.CheckActivePointsOnly.Text = "Medtag kun aktive punkter?"
            Me.CheckIncludeAnalysisSamples.Text = "Medtag analyseprøver?"
            Me.CheckActiveSamplesOnly.Text = "Medtag kun aktive analyseprøver?"
            Me.CheckIncludeWaterLevels.Text = "Medtag pejlinger?"
            Me.CheckIncludeDocuments.Text = "Medtag datafiler og profiler?"

            Me.bSearch.Text = "Søg"
            Me.bSynchronize.Text = "Synkroniser"
            Me.bExit.Text = "Exit"

            dbMisc.AddDataRow(dTab, 0, "")
            dbMisc.AddDataRow(dTab, 1, "Overfør Lokaliteter fra Jar til CalraVan Projekter")
            dbMisc.AddDataRow(dTab, 2, "Overfør Projekter fra CalraVan til CalraVan")
            dbMisc.AddDataRow(dTab, 9, "Fusionere CalraVan Punkter")
            dbMisc.AddDataRow(dTab, 3, "Overfør Projekter fra CalraVan til Jupiter - Lokaliteter")
            dbMisc.AddDataRow(dTab, 4, "Overfør Lokaliteter fra Jupiter til CalraVan - Projekter")
            dbMisc.AddDataRow(dTab, 5, "Overfør Projektdata fra CalraVan til Jar")

            Me.LblDataOwnerList.Text = "Dataejer"
        Else
            Me.Text = "Synchronize Projects"
            Me.lblImportDef.Text = "Import Type:"
            Me.lblDB1.Text = "Database 1 (From):"
            Me.lblDB2.Text = "Database 2 (To):"
            Me.lblSearch.Text = "Search String:" & vbCrLf & "(Wildcard = %)"
            Me.lblNewData.Text = "Data in 1. not in 2"
            Me.lblModifiedData.Text = "Modified Data"
            Me.lblDeletedData.Text = "Data in 2. not in 1."

            Me.ActiveFilter.Text = "Display new or modified data only?"
            Me.CompareUsingProjectNo.Text = "Compare data using project no., point no., sample no. etc.?"
            Me.CheckAllowInserts.Text = "Allow insert of new rows?"
            Me.CheckAllowUpdates.Text = "Allow updates of existing rows?"
            Me.CheckOverwriteIfNull.Text = "Overwrite data with null values?"
            Me.CheckPointsOnly.Text = "Project and point information only?"
            Me.CheckUpdateCoordinatesOnly.Text = "Update coordinates only?"
            Me.CheckActivePointsOnly.Text = "Active points only?"
            Me.CheckIncludeAnalysisSamples.Text = "Include analysis samples?"
            Me.CheckActiveSamplesOnly.Text = "Active analysis samples only?"
            Me.CheckIncludeWaterLevels.Text = "Include water levels?"
            Me.CheckIncludeDocuments.Text = "Include data files og logs?"

            Me.bSearch.Text = "Search"
            Me.bSynchronize.Text = "Synchronize"
            Me.bExit.Text = "Exit"

            dbMisc.AddDataRow(dTab, 0, "")
            dbMisc.AddDataRow(dTab, 1, "Move Locations from Jar to CalraVan Projects")
            dbMisc.AddDataRow(dTab, 2, "Move Projects from CalraVan to CalraVan")
            dbMisc.AddDataRow(dTab, 9, "Merge CalraVan Punkter")
            dbMisc.AddDataRow(dTab, 3, "Move Projects from CalraVan to Jupiter - Locations")
            dbMisc.AddDataRow(dTab, 4, "Move Locations from Jupiter to CalraVan - Projects")
            dbMisc.AddDataRow(dTab, 5, "Move Analysis from CalraVan to Jar")

            Me.LblDataOwnerList.Text = "Data Owner"
        End If
        ' ValueMember must name the integer column, so that the FormLoad code can select a mode by
        ' number (1, 2 or InitialRunMode).
        Me.RunMode.DataSource = dTab
        Me.RunMode.ValueMember = "RunMode"
        Me.RunMode.DisplayMember = "Description"

        ' The data-owner codes are the same in both languages, and only the descriptions carry the
        ' long names.
        Dim dTab1 As New DataTable
        dTab1.Columns.Add("Code", GetType(String))
        dTab1.Columns.Add("Description", GetType(String))
        dbMisc.AddDataRow(dTab1, "BB", "Brøndborer (BB)")
        dbMisc.AddDataRow(dTab1, "GE", "GEUS (GE)")
        dbMisc.AddDataRow(dTab1, "KO", "Kommune (KO)")
        dbMisc.AddDataRow(dTab1, "MC", "Miljøcenter (MC)")
        dbMisc.AddDataRow(dTab1, "MS", "Miljøstyrelsen (MS)")
        dbMisc.AddDataRow(dTab1, "NS", "Naturstyrelsen (NS)")
        dbMisc.AddDataRow(dTab1, "RE", "Region (RE)")
        dbMisc.AddDataRow(dTab1, "RG", "Rådgiver (RG)")
        dbMisc.AddDataRow(dTab1, "VV", "Vandværk (VV)")
        Me.DataOwnerList.DataSource = dTab1
        Me.DataOwnerList.ValueMember = "Code"
        Me.DataOwnerList.DisplayMember = "Description"
        ' "RE" is selected by default, because the code is the ValueMember.
        Me.DataOwnerList.SelectedValue = "RE"

        ' When the form is hosted inside another control, the localized title is copied up to that
        ' control so that it shows there too.
        If Not IsNothing(Me.Parent) Then Me.Parent.Text = Me.Text
    End Sub

    Private Sub FormMerge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormLoad()
        ' Only the second width assignment takes effect: lblDB1A spans split panels 2 and 3
        ' together, and lblDB2A starts where panel 2 starts.
        lblDB1A.Width = Me.RadSplitContainer.SplitPanels(2).Left - 10
        lblDB1A.Width = Me.RadSplitContainer.SplitPanels(2).Width + Me.RadSplitContainer.SplitPanels(3).Width
        lblDB2A.Left = Me.RadSplitContainer.Left + Me.RadSplitContainer.SplitPanels(2).Left
    End Sub

    ''' <summary>
    ''' Passing -1, the default, keeps the stored InitialRunMode. Any value of 0 or more replaces it
    ''' before the setup runs.
    ''' </summary>
    Public Sub FormLoad(Optional InitialRunMode As Integer = -1)
        Try
            If InitialRunMode > -1 Then
                Me.InitialRunMode = InitialRunMode
            End If

            ' Only DBTree1 is given the FilterNode predicate, so filtering applies to the source
            ' tree alone.
            Me.DBTree1.TreeViewElement.FilterPredicate = AddressOf FilterNode
            Me.DBTree1.Nodes.Clear()
            Me.PropertyGrid1.SelectedObject = Nothing
            Me.DBTree2.Nodes.Clear()
            Me.PropertyGrid2.SelectedObject = Nothing

            ' With no live data form, the method returns here, after the trees are cleared. In
            ' that case the final InitialRunMode assignment is skipped.
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                Exit Sub
            ElseIf cFormData.DB.DBFormat.DBFormat = "CalraVan" Then
                Me.RunMode.SelectedValue = 2
                ' The handler is called directly, so that its setup for mode 2 is finished before
                ' the source database and search text are filled in.
                RunMode_SelectedValueChanged(Nothing, Nothing)
                Me.DBName1.SelectedValue = cFormData.DB.DBShort
                Me.SearchText.Text = ""
                ' Builds a comma-separated list of quoted project numbers with no duplicates. For
                ' example, rows P1, P2, p1 give "'P1','P2'", since the case-insensitive InStr
                ' finds 'p1' already present. The quotes also stop 'P1' from matching inside
                ' 'P10'.
                If cFormData.DTab.Columns.Contains("ProjectNo") Then
                    For Each DataRow In cFormData.DataRows
                        Dim SearchCriteria As String = "'" + DataRow("ProjectNo") + "'"
                        If Me.SearchText.Text = "" Then
                            Me.SearchText.Text = "'" + DataRow("ProjectNo") + "'"
                        Else
                            If InStr(Me.SearchText.Text, SearchCriteria) = 0 Then
                                Me.SearchText.Text = Me.SearchText.Text + ",'" + DataRow("ProjectNo") + "'"
                            End If
                        End If
                    Next
                End If
                ' The point of the data form's current row becomes the target point, but only when
                ' that row exists and has a PointId column.
                If cFormData.DTab.Columns.Contains("PointId") Then
                    If Not IsNothing(cFormData.DataRow) Then
                        Me.TargetPointId = cFormData.DataRow("PointId")
                    End If
                End If
                Dim DockWindow As Telerik.WinControls.UI.Docking.DockWindow
                ' Picks the first docked FormPage3 whose database differs from the one chosen in
                ' DBName1 and makes it the destination. Only the first child control of each dock
                ' window is checked.
                For Each DockWindow In cFormMain.DockMain.DockWindows
                    If DockWindow.HasChildren Then
                        Dim cControl As Object = DockWindow.Controls(0)
                        If TypeOf (cControl) Is FormPage3 Then
                            Dim FormDataMain_1 As FormPage3 = DirectCast(cControl, FormPage3)
                            If Not IsNothing(FormDataMain_1.DB) AndAlso Not IsNothing(Me.DBName1.SelectedItem) Then
                                ' The short names are compared, not the objects. A page showing
                                ' the same database as the source is therefore never picked as the
                                ' destination.
                                If FormDataMain_1.DB.DBShort <> DirectCast(Me.DBName1.SelectedItem.DataBoundItem, MetaDataUtilities2.DB).DBShort Then
                                    Me.DBName2.SelectedValue = FormDataMain_1.DB.DBShort
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
            ElseIf cFormData.DB.DBFormat.DBFormat = "Jar" Then
                ' A Jar source fixes mode 1, mirroring the mode-2 setup for CalraVan sources.
                Me.RunMode.SelectedValue = 1
                RunMode_SelectedValueChanged(Nothing, Nothing)
                Me.DBName1.SelectedValue = cFormData.DB.DBShort
                Me.SearchText.Text = ""
                ' This is the same duplicate-free quoted list as for projects, built from the
                ' Lokalitet column.
                If cFormData.DTab.Columns.Contains("Lokalitet") Then
                    For Each DataRow In cFormData.DataRows
                        Dim SearchCriteria As String = "'" + DataRow("Lokalitet") + "'"
                        If Me.SearchText.Text = "" Then
                            Me.SearchText.Text = "'" + DataRow("Lokalitet") + "'"
                        Else
                            If InStr(Me.SearchText.Text, SearchCriteria) = 0 Then
                                Me.SearchText.Text = Me.SearchText.Text + "," + SearchCriteria
                            End If
                        End If
                    Next
                End If
            End If

            ' This runs after the source-specific branch, so a mode set there is replaced by
            ' InitialRunMode whenever the method gets this far.
            Me.RunMode.SelectedValue = Me.InitialRunMode
        Catch ex As Exception
            ' Any failure during setup is reported in a message box with the full exception text,
            ' and the form stays open.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This repeats the label layout from the Load handler, so the headers follow the split panels
    ''' whenever the form size changes.
    ''' </summary>
    Private Sub FormMerge_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            lblDB1A.Width = Me.RadSplitContainer.SplitPanels(2).Left - 10
            lblDB1A.Width = Me.RadSplitContainer.SplitPanels(2).Width + Me.RadSplitContainer.SplitPanels(3).Width
            lblDB2A.Left = Me.RadSplitContainer.Left + Me.RadSplitContainer.SplitPanels(2).Left
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bSearch_Click(sender As Object, e As EventArgs) Handles bSearch.Click
        ' The button always calls Search with False.
        Search(False)
    End Sub

End Class
