' Reconfigures the synchronization form whenever the run mode changes: each mode number decides
' which options the user may edit, forces some check boxes to fixed values, and picks the database
' format that fills the source list DBName1 and the target list DBName2. A list is rebuilt only
' when its Tag, which records the format it was last filled with, differs from the format the mode
' needs, so a user's selection survives a switch between modes that share a format. Most modes
' then look through the main window's docked pages for an open FormPage3 whose database has the
' target format and preselect it in DBName2. Option Compare Text makes the string comparisons here
' case-insensitive, including the Tag, format and DBShort checks. Every integer mode ends by
' running the CheckPointsOnly handler.
Option Compare Text
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2
Imports DBUtilities
Imports Telerik.WinControls.UI.Docking
Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs on every change of RunMode. The branches are keyed on the integer values 1, 2, 9, 3, 4,
    ''' 5 and 8; any other integer leaves all controls as they were and only reaches the final
    ''' CheckPointsOnly call.
    ''' </summary>
    Private Sub RunMode_SelectedValueChanged(sender As Object, e As EventArgs) Handles RunMode.SelectedValueChanged
        Try
            ' When SelectedValue is not an Integer, for example Nothing while no item is selected,
            ' the handler changes nothing at all.
            If TypeOf RunMode.SelectedValue Is Integer Then
                ' Mode 1: the source list holds Jar databases and the target list holds CalraVan
                ' databases. Every option is disabled, so the run uses whatever checked values the
                ' options already had.
                If RunMode.SelectedValue = 1 Then
                    'Group B
                    'Can only happen when current database is source and not synchronized 
                    ' Run as Jupiter database - select only data registered by point or project
                    ProjectList.Enabled = False
                    LblProject.Enabled = False
                    CompareUsingProjectNo.Enabled = False
                    'We can't use project number (NAVN) to find Point in Jupiter db
                    CheckAllowInserts.Enabled = False
                    CheckAllowUpdates.Enabled = False
                    CheckOverwriteIfNull.Enabled = False
                    CheckPointsOnly.Enabled = False
                    CheckActivePointsOnly.Enabled = False
                    SearchUsingCoordinates.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = False
                    CheckActiveSamplesOnly.Enabled = False
                    CheckIncludeWaterLevels.Enabled = False
                    CheckIncludeDocuments.Enabled = False
                    CheckSaveJupiterkeys.Enabled = False
                    ' The list is refilled only when it has no data source yet or its Tag shows it
                    ' was filled for another format; otherwise the existing list and its current
                    ' selection are kept.
                    If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "Jar" Then
                        Try
                            ' A failure in DBList or in the binding is swallowed here. Tag is
                            ' assigned last, so a list whose binding failed keeps its old Tag and
                            ' is refilled on the next mode change.
                            DBName1.DataSource = DBList("Jar")
                            DBName1.ValueMember = "DBShort"
                            DBName1.DisplayMember = "DBShort"
                            DBName1.Tag = "Jar"
                        Catch ex As Exception
                        End Try
                    End If
                    If IsNothing(DB2) OrElse DBName2.Tag <> "CalraVan" Then
                        Try
                            ' The target list gets CalraVan databases, and its Tag is set to
                            ' CalraVan so later modes that also target CalraVan keep it.
                            DBName2.DataSource = DBList("CalraVan")
                            DBName2.ValueMember = "DBShort"
                            DBName2.DisplayMember = "DBShort"
                            DBName2.Tag = "CalraVan"
                        Catch ex As Exception
                        End Try
                    End If
                    ' Preselects a default target: the first docked FormPage3 with an open
                    ' CalraVan database wins and the loop stops. If no page matches, DBName2 keeps
                    ' whatever selection it already had.
                    For Each window As DockWindow In cFormMain.DockMain.DockWindows
                        If window.HasChildren Then
                            ' Only the first child control of each dock window is examined, so a
                            ' FormPage3 hosted anywhere else in the window is not found.
                            Dim form = window.Controls(0)
                            If TypeOf form Is FormPage3 Then
                                Dim page = CType(form, FormPage3)
                                If Not IsNothing(page.DB) Then
                                    If page.DB.DBFormat.DBFormat = "CalraVan" Then
                                        DBName2.SelectedValue = page.DB.DBShort
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                ElseIf RunMode.SelectedValue = 2 Then
                    'Group B - synchronize from active source to target
                    'Can only happen when current database is source and not synchronized 
                    ' Run as Jupiter database - select only data registered by point or project
                    ProjectList.Enabled = False
                    LblProject.Enabled = False
                    ' Mode 2 copies CalraVan to CalraVan, so unlike mode 1 the insert, update,
                    ' overwrite and project-number options are left for the user to choose.
                    CompareUsingProjectNo.Enabled = True
                    CheckAllowInserts.Enabled = True
                    CheckAllowUpdates.Enabled = True
                    CheckOverwriteIfNull.Enabled = True
                    CheckPointsOnly.Enabled = True
                    ' Mode 2 always starts with the points-only restriction cleared, whatever the
                    ' previous mode left there; the user can tick it again.
                    CheckPointsOnly.Checked = False
                    CheckActivePointsOnly.Enabled = True
                    SearchUsingCoordinates.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    CheckIncludeDocuments.Enabled = False
                    ' Documents are always included in mode 2 and the box is locked so the user
                    ' cannot exclude them.
                    CheckIncludeDocuments.Checked = True
                    CheckSaveJupiterkeys.Enabled = False
                    ' Both lists need CalraVan in this mode; coming from mode 4, for example, the
                    ' source list's Tag is JupiterXL and so it is refilled, while the target list,
                    ' already tagged CalraVan, is kept.
                    If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "CalraVan" Then
                        Try
                            DBName1.DataSource = DBList("CalraVan")
                            DBName1.ValueMember = "DBShort"
                            DBName1.DisplayMember = "DBShort"
                            DBName1.Tag = "CalraVan"
                        Catch ex As Exception
                        End Try
                    End If
                    If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "CalraVan" Then
                        Try
                            DBName2.DataSource = DBList("CalraVan")
                            DBName2.ValueMember = "DBShort"
                            DBName2.DisplayMember = "DBShort"
                            DBName2.Tag = "CalraVan"
                        Catch ex As Exception
                        End Try
                    End If
                    For Each window As DockWindow In cFormMain.DockMain.DockWindows
                        If window.HasChildren Then
                            Dim form = window.Controls(0)
                            If TypeOf form Is FormPage3 Then
                                Dim page = CType(form, FormPage3)
                                If Not IsNothing(page.DB) Then
                                    ' The docked database must differ from the one selected as
                                    ' source. Example: with source A selected and CalraVan pages
                                    ' for A and B docked in that order, A is skipped and B becomes
                                    ' the target. With no source selected, no page qualifies and
                                    ' the target is not changed.
                                    If page.DB.DBFormat.DBFormat = "CalraVan" AndAlso
                                            Not IsNothing(DBName1.SelectedItem) AndAlso page.DB.DBShort <> CType(DBName1.SelectedItem.DataBoundItem, DB).DBShort Then
                                        DBName2.SelectedValue = page.DB.DBShort
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                ElseIf RunMode.SelectedValue = 9 Then
                    'Group B - synchronize from active source to target - no jupiterkeys compare
                    'Can only happen when current database is source and not synchronized 
                    ' Run as Jupiter database - select only data registered by point or project
                    ProjectList.Enabled = False
                    LblProject.Enabled = False
                    CompareUsingProjectNo.Enabled = True
                    CheckAllowInserts.Enabled = True
                    CheckAllowUpdates.Enabled = True
                    CheckOverwriteIfNull.Enabled = True
                    ' Mode 9 locks the points-only box without assigning Checked, so it keeps
                    ' whatever value the previous mode gave it.
                    CheckPointsOnly.Enabled = False
                    CheckActivePointsOnly.Enabled = True
                    SearchUsingCoordinates.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    ' The documents box is locked here too, but its checked value is also left as
                    ' it was.
                    CheckIncludeDocuments.Enabled = False
                    CheckSaveJupiterkeys.Enabled = False
                    If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "CalraVan" Then
                        Try
                            DBName1.DataSource = DBList("CalraVan")
                            DBName1.ValueMember = "DBShort"
                            DBName1.DisplayMember = "DBShort"
                            DBName1.Tag = "CalraVan"
                        Catch ex As Exception
                        End Try
                    End If
                    If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "CalraVan" Then
                        Try
                            DBName2.DataSource = DBList("CalraVan")
                            DBName2.ValueMember = "DBShort"
                            DBName2.DisplayMember = "DBShort"
                            DBName2.Tag = "CalraVan"
                        Catch ex As Exception
                        End Try
                    End If
                    ' Mode 9 does not scan the docked pages. It calls the source list's change
                    ' handler directly, passing this event's sender and arguments.
                    DBName1_SelectedValueChanged(sender, e)
                ElseIf RunMode.SelectedValue = 3 Then
                    'Group B - synchronize point and samples from active source to Jupiterdatabase
                    'Can only happen when current database is source and not synchronized
                    'Run as Jupiter database - select only data registered by point or project
                    ProjectList.Enabled = False
                    LblProject.Enabled = False
                    CompareUsingProjectNo.Enabled = True
                    ' Mode 3 writes into a JupiterXL target, so insert, update and overwrite are
                    ' locked and coordinate search and Jupiter key saving become available.
                    CheckAllowInserts.Enabled = False
                    CheckAllowUpdates.Enabled = False
                    CheckOverwriteIfNull.Enabled = False
                    CheckPointsOnly.Enabled = True
                    ' Mode 3 starts with points-only ticked, but the box stays enabled so the user
                    ' can clear it.
                    CheckPointsOnly.Checked = True
                    CheckActivePointsOnly.Enabled = True
                    SearchUsingCoordinates.Enabled = True
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    CheckIncludeDocuments.Enabled = True
                    ' Documents start excluded in mode 3 and can be ticked by the user.
                    CheckIncludeDocuments.Checked = False
                    CheckSaveJupiterkeys.Enabled = True
                    ' Saving Jupiter keys starts ticked in mode 3, and mode 3 is the only branch
                    ' that enables this box.
                    CheckSaveJupiterkeys.Checked = True
                    If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "CalraVan" Then
                        Try
                            DBName1.DataSource = DBList("CalraVan")
                            DBName1.ValueMember = "DBShort"
                            DBName1.DisplayMember = "DBShort"
                            DBName1.Tag = "CalraVan"
                        Catch ex As Exception
                        End Try
                    End If
                    ' Only mode 3 and mode 8 put JupiterXL databases in the target list.
                    If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "JupiterXL" Then
                        Try
                            DBName2.DataSource = DBList("JupiterXL")
                            DBName2.ValueMember = "DBShort"
                            DBName2.DisplayMember = "DBShort"
                            DBName2.Tag = "JupiterXL"
                        Catch ex As Exception
                        End Try
                    End If
                    For Each window As DockWindow In cFormMain.DockMain.DockWindows
                        If window.HasChildren Then
                            Dim form = window.Controls(0)
                            If TypeOf form Is FormPage3 Then
                                Dim page = CType(form, FormPage3)
                                If Not IsNothing(page.DB) Then
                                    ' The default target is the first docked page with an open
                                    ' JupiterXL database. The source selection is not compared
                                    ' here, because the source list holds CalraVan databases.
                                    If page.DB.DBFormat.DBFormat = "JupiterXL" Then
                                        DBName2.SelectedValue = page.DB.DBShort
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                ElseIf RunMode.SelectedValue = 4 Then
                    'Run as Jupiter database - select only data registered by point or project
                    ProjectList.Enabled = True
                    ' Modes 4 and 5 are the only ones that enable the project list and its label;
                    ' both read from a JupiterXL source into a CalraVan target and configure the
                    ' options identically.
                    LblProject.Enabled = True
                    CompareUsingProjectNo.Enabled = False
                    'We can't use project number (NAVN) to find Point in Jupiter db
                    CheckAllowInserts.Enabled = False
                    CheckAllowUpdates.Enabled = False
                    CheckOverwriteIfNull.Enabled = False
                    CheckPointsOnly.Enabled = True
                    ' Points-only starts cleared but stays editable, and active-points-only is
                    ' locked in this mode.
                    CheckPointsOnly.Checked = False
                    CheckActivePointsOnly.Enabled = False
                    SearchUsingCoordinates.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    CheckIncludeDocuments.Enabled = True
                    CheckIncludeDocuments.Checked = False
                    CheckSaveJupiterkeys.Enabled = False
                    ' Switching between modes 4 and 5 leaves both lists as they are, because their
                    ' Tags already read JupiterXL and CalraVan; the user's source and target
                    ' choices therefore carry over.
                    If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "JupiterXL" Then
                        Try
                            DBName1.DataSource = DBList("JupiterXL")
                            DBName1.ValueMember = "DBShort"
                            DBName1.DisplayMember = "DBShort"
                            DBName1.Tag = "JupiterXL"
                        Catch ex As Exception
                        End Try
                    End If
                    If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "CalraVan" Then
                        Try
                            DBName2.DataSource = DBList("CalraVan")
                            DBName2.ValueMember = "DBShort"
                            DBName2.DisplayMember = "DBShort"
                            DBName2.Tag = "CalraVan"
                        Catch ex As Exception
                        End Try
                    End If
                    ' Same default-target scan as mode 1: the first docked CalraVan database is
                    ' preselected as target.
                    For Each window As DockWindow In cFormMain.DockMain.DockWindows
                        If window.HasChildren Then
                            Dim form = window.Controls(0)
                            If TypeOf form Is FormPage3 Then
                                Dim page = CType(form, FormPage3)
                                If Not IsNothing(page.DB) Then
                                    If page.DB.DBFormat.DBFormat = "CalraVan" Then
                                        DBName2.SelectedValue = page.DB.DBShort
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                ElseIf RunMode.SelectedValue = 5 Then
                    'Create data model against active database - select only data registered by point or project
                    ProjectList.Enabled = True
                    ' Mode 5 sets the project list and every option exactly as mode 4 does and
                    ' fills the lists with the same formats.
                    LblProject.Enabled = True
                    CompareUsingProjectNo.Enabled = False
                    'We can't use project number (NAVN) to find Point in Jupiter db
                    CheckAllowInserts.Enabled = False
                    CheckAllowUpdates.Enabled = False
                    CheckOverwriteIfNull.Enabled = False
                    CheckPointsOnly.Enabled = True
                    CheckPointsOnly.Checked = False
                    CheckActivePointsOnly.Enabled = False
                    SearchUsingCoordinates.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    CheckIncludeDocuments.Enabled = True
                    CheckIncludeDocuments.Checked = False
                    CheckSaveJupiterkeys.Enabled = False
                    If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "JupiterXL" Then
                        Try
                            DBName1.DataSource = DBList("JupiterXL")
                            DBName1.ValueMember = "DBShort"
                            DBName1.DisplayMember = "DBShort"
                            DBName1.Tag = "JupiterXL"
                        Catch ex As Exception
                        End Try
                    End If
                    If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "CalraVan" Then
                        Try
                            DBName2.DataSource = DBList("CalraVan")
                            DBName2.ValueMember = "DBShort"
                            DBName2.DisplayMember = "DBShort"
                            DBName2.Tag = "CalraVan"
                        Catch ex As Exception
                        End Try
                    End If
                    ' The target is again the first docked CalraVan database, with no check
                    ' against the source selection.
                    For Each window As DockWindow In cFormMain.DockMain.DockWindows
                        If window.HasChildren Then
                            Dim form = window.Controls(0)
                            If TypeOf form Is FormPage3 Then
                                Dim page = CType(form, FormPage3)
                                If Not IsNothing(page.DB) Then
                                    If page.DB.DBFormat.DBFormat = "CalraVan" Then
                                        DBName2.SelectedValue = page.DB.DBShort
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                ElseIf RunMode.SelectedValue = 8 Then
                    'UpdateDB - select only data registered by point or project
                    ProjectList.Enabled = False
                    LblProject.Enabled = False
                    ' Mode 8 locks the project list along with the insert, update, overwrite and
                    ' project-number options, leaving only the points, samples, water level and
                    ' document choices open.
                    CompareUsingProjectNo.Enabled = False
                    'We can't use project number (NAVN) to find Point in Jupiter db
                    CheckAllowInserts.Enabled = False
                    CheckAllowUpdates.Enabled = False
                    CheckOverwriteIfNull.Enabled = False
                    CheckPointsOnly.Enabled = True
                    CheckPointsOnly.Checked = False
                    CheckActivePointsOnly.Enabled = False
                    SearchUsingCoordinates.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    CheckIncludeDocuments.Enabled = True
                    CheckIncludeDocuments.Checked = False
                    If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "JupiterXL" Then
                        Try
                            DBName1.DataSource = DBList("JupiterXL")
                            DBName1.ValueMember = "DBShort"
                            DBName1.DisplayMember = "DBShort"
                            DBName1.Tag = "JupiterXL"
                        Catch ex As Exception
                        End Try
                    End If
                    ' Both lists hold JupiterXL databases in this mode, so the same database could
                    ' appear as both source and target; the scan below avoids defaulting to that.
                    If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "JupiterXL" Then
                        Try
                            DBName2.DataSource = DBList("JupiterXL")
                            DBName2.ValueMember = "DBShort"
                            DBName2.DisplayMember = "DBShort"
                            DBName2.Tag = "JupiterXL"
                        Catch ex As Exception
                        End Try
                    End If
                    For Each window As DockWindow In cFormMain.DockMain.DockWindows
                        If window.HasChildren Then
                            Dim form = window.Controls(0)
                            If TypeOf form Is FormPage3 Then
                                Dim page = CType(form, FormPage3)
                                If Not IsNothing(page.DB) Then
                                    ' As in mode 2, a docked JupiterXL database is chosen only
                                    ' when it differs from the selected source; with nothing
                                    ' selected in DBName1 no target is preselected.
                                    If page.DB.DBFormat.DBFormat = "JupiterXL" AndAlso
                                            Not IsNothing(DBName1.SelectedItem) AndAlso page.DB.DBShort <> CType(DBName1.SelectedItem.DataBoundItem, DB).DBShort Then
                                        DBName2.SelectedValue = page.DB.DBShort
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
                ' Called directly so the points-only logic runs after every integer mode,
                ' including modes 1 and 9 where Checked is never assigned and mode 2 where it may
                ' already have been cleared.
                CheckPointsOnly_CheckedChanged(sender, e)
            End If
        Catch ex As Exception
            ' Any exception outside the inner Try blocks, such as one from the dock scan, a cast
            ' or a called handler, is shown in full in a message box. Controls changed before the
            ' failure keep their new state.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
